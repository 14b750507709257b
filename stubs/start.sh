#!/usr/bin/env bash
# Starts the controller stand-in on a pseudo-terminal and the program joined to it; when the
# program exits, the stand-in stops.
#   stubs/start.sh [--usb] [REGISTER-FILE]
# --usb: the program talks over its USB link (ComPort "USB"), carried to the stand-in by
# stubs/USB_HID.vb over HATC60_USB_PORT. REGISTER-FILE defaults to stubs/HATC60.registers.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
usb=no
[ "${1:-}" = "--usb" ] && { usb=yes; shift; }
registers=$(realpath "${1:-$root/stubs/HATC60.registers}")
app=$root/src/bin/Debug/net48
device=$root/stubs/HATC60Device/bin/Debug/net48/HATC60Device.exe
[ -f "$app/HATC60.exe" ] || dotnet build "$root/src" -nologo -v q
[ -f "$device" ] || dotnet build "$root/stubs/HATC60Device" -nologo -v q

export MONO_CONFIG=$(bash "$root/stubs/mono-config.sh") MONO_IOMAP=all
link=$(mktemp -u "${TMPDIR:-/tmp}/hatc60-tty.XXXXXX")
args=("$registers")
port=$link
if [ $usb = yes ]; then
    args=(--any-address "$registers")
    port=USB
    export HATC60_USB_PORT=$link
fi
socat PTY,link="$link",raw,echo=0 EXEC:"mono $device ${args[*]}" &
socat_pid=$!
trap 'kill $socat_pid 2>/dev/null || true' EXIT
while [ ! -e "$link" ]; do sleep 0.1; done

# ComPort is a setting: the copy beside the program and the one the program saved on closing.
for config in "$app/Config.xml" /usr/share/HATC60/HATC60/*/Config.xml; do
    [ -f "$config" ] && sed -i "s#<ComPort>.*</ComPort>#<ComPort>$port</ComPort>#" "$config"
done
cd "$app"
if [ -n "${DISPLAY:-}" ]; then mono HATC60.exe; else xvfb-run -a mono HATC60.exe; fi
