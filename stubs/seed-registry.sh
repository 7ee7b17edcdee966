#!/bin/bash
# Stand-in for the registry keys that Windows always has: Mono's registry (kept under
# $HOME/.mono/registry) starts empty, and DisableCompatMode and every NavigateTo open these keys.
# Mono looks keys up in lower case.
for key in "software/microsoft/windows/currentversion/internet settings" \
           "software/microsoft/internet explorer/main" \
           "software/microsoft/windows/currentversion/explorer/user shell folders"; do
    mkdir -p "$HOME/.mono/registry/CurrentUser/$key"
done
