#!/bin/sh
# Start of the viewer as the outside calculation program does it, here with its stand-in
# (stubs/BoxStandIn): ./run.sh [3d] [sample file in out/samples]
#   ./run.sh          opens the main window with the sample input and draws both drawings
#   ./run.sh 3d       opens only the 3D view of the sample (StartUp3D)
cd "$(dirname "$0")/out" || exit 1
export DRAFT_MAN_LINKED_KEY=BOX-STANDIN-1
export MONO_IOMAP=all
if [ "$1" = "3d" ]; then
   exec mono Drm2DView.exe ExtensionDll.xml "samples/${2:-box-ok.box}" StartUp3D
fi
exec mono Drm2DView.exe ExtensionDll.xml "samples/${1:-box-ok.box}"
