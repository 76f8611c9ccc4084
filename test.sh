#!/bin/sh
# The test command: builds and runs the tests under Mono on a virtual display.
cd "$(dirname "$0")"
exec xvfb-run -a -s "-screen 0 1280x1024x24" env MONO_IOMAP=all dotnet test X10Receiver.NET.slnx "$@"
