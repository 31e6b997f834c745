#!/bin/bash
# Builds Film_Crop and starts it under Mono, or with "test" builds it and runs the tests, with the
# stand-ins from stubs/: the preload library that hands a started .bat to the cmd stand-in and a URL
# to xdg-open, and Debian's ffmpeg as ffmpeg.exe beside Film_Crop.exe. Under Xvfb where there is no
# display, kept from resetting when its first client closes, as a reset can refuse the next client.
set -e
here=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$here/stubs/bin"
gcc -shared -fPIC -o "$here/stubs/bin/shellexec.so" "$here/stubs/shellexec.c" -ldl
export LD_PRELOAD="$here/stubs/bin/shellexec.so" COMSPEC="$here/stubs/cmd" MONO_IOMAP=all
display() { if [ -n "$DISPLAY" ]; then "$@"; else xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" "$@"; fi; }
if [ "$1" = test ]; then
  display dotnet test "$here/tests/FilmCrop.Tests.vbproj"
else
  dotnet build "$here/src/FilmCrop.vbproj"
  ln -sf "$(command -v ffmpeg)" "$here/src/bin/Debug/net48/ffmpeg.exe"
  display mono "$here/src/bin/Debug/net48/Film_Crop.exe"
fi
