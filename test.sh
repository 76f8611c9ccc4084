#!/bin/sh
# The test command: builds and runs the tests under Mono on a virtual display; a test that
# hangs (a dialog nobody answers) fails the run after ten minutes.
cd "$(dirname "$0")"
# The server stand-in is reached through this proxy port (tests start it there).
export http_proxy=http://127.0.0.1:8011
exec xvfb-run -a -s "-screen 0 1280x1024x24" env MONO_IOMAP=all dotnet test X10Receiver.NET.slnx \
    --blame-hang-timeout 10m --blame-hang-dump-type none "$@"
