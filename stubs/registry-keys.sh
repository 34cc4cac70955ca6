#!/usr/bin/env bash
# Stand-in for what Windows's registry always holds: creates HKEY_LOCAL_MACHINE\Software and
# HKEY_CLASSES_ROOT\Folder\shell in Mono's file registry, which starts without them.
# Mono keeps a key as a folder with a lower-case name under MONO_REGISTRY_PATH (else /etc/mono/registry).
store=${MONO_REGISTRY_PATH:-/etc/mono/registry}
mkdir -p "$store/LocalMachine/software" "$store/ClassesRoot/folder/shell"
