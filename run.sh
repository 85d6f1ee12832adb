#!/bin/sh
# Builds the program, starts the VIES stand-in (stubs/vies) on 127.0.0.1:8711, the URL in VatCheckService.exe.config,
# then the program under Mono; the stand-in stops when the program ends. Without a desktop it runs under xvfb-run.
cd "$(dirname "$0")" || exit 1
dotnet build VatCheckService.slnx -nologo -v q || exit 1
mono stubs/vies/bin/Debug/net48/vies.exe 8711 &
VIES=$!
trap 'kill $VIES 2>/dev/null' EXIT
export MONO_IOMAP=all
PROGRAM=VatCheckService/bin/Debug/net48/VatCheckService.exe
if [ -n "$DISPLAY" ]; then mono "$PROGRAM"; else xvfb-run -a -s "-screen 0 1280x1024x24" mono "$PROGRAM"; fi
