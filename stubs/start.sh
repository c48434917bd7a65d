#!/usr/bin/env bash
# Stand-in for the FS9 installation that this machine lacks: stubs/fs9 is laid out like one,
# with the gauge's route folder Gauges/AS_CL2/routes and its route index AS_RTE.txt. This script
# builds the program, gives Mono's registry (in a folder of its own, never the machine's store)
# the "EXE Path" value that Form1_Load reads, pointing at stubs/fs9, and starts the program.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/../src/PLN2AS.vbproj" -nologo -v q
export MONO_REGISTRY_PATH="$here/.registry"
key="$MONO_REGISTRY_PATH/LocalMachine/software/microsoft/microsoft games/flight simulator/9.0"
mkdir -p "$key"
printf '<values><value name="EXE Path" type="string">%s</value></values>\n' "$here/fs9" > "$key/values.xml"
export MONO_IOMAP=all
exec mono "$here/../src/bin/Debug/net48/PLN2AS.exe"
