#!/usr/bin/env bash
# Prints the path of a copy of Mono's config in which MonoPosixHelper's set_signal is looked up
# in libc: Mono's SerialPort.Open then works on a pseudo-terminal (it cannot set DTR there).
# Use it as MONO_CONFIG.
set -euo pipefail
config=${TMPDIR:-/tmp}/hatc60-mono-config
sed '/<dllmap dll="MonoPosixHelper"/i <dllmap dll="MonoPosixHelper" os="!windows"><dllentry dll="libc.so.6" name="set_signal" target="abs"/></dllmap>' /etc/mono/config > "$config"
echo "$config"
