#!/bin/bash
# Starts the add-in in the Word stand-in, with the registration stand-in beside it. Installs
# StoryPlannerTool/ into the AppData folder first when it is not there yet, as an installer would.
set -e
cd "$(dirname "$0")"
dotnet build stubs/RegisterPurchase/RegisterPurchase.vbproj -nologo -v q
APPDATA="${XDG_CONFIG_HOME:-$HOME/.config}"
[ -d "$APPDATA/StoryPlannerTool" ] || { mkdir -p "$APPDATA"; cp -r StoryPlannerTool "$APPDATA/"; }
export MONO_IOMAP=all
mono stubs/RegisterPurchase/bin/Debug/net48/RegisterPurchase.exe &
trap "kill $!" EXIT
mono src/bin/Debug/net48/WordStandIn.exe src/bin/Debug/net48/StoryPlannerToolsAddinVSTO2010.dll
