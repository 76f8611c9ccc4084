#!/bin/sh
# The test command: builds and runs the tests under Mono on a virtual display; a test that
# hangs (a dialog nobody answers) fails the run after ten minutes.
cd "$(dirname "$0")"
# The server stand-in is reached through this proxy port (tests start it there).
export http_proxy=http://127.0.0.1:8011
# On a native crash Mono's handler would start gdb and can deadlock doing so; this ends it at once.
export MONO_DEBUG=no-gdb-backtrace
log=$(mktemp)
for try in 1 2 3; do
    { xvfb-run -a -s "-screen 0 1280x1024x24" env MONO_IOMAP=all dotnet test X10Receiver.NET.slnx \
        --blame-hang-timeout 10m --blame-hang-dump-type none "$@"; echo $? > "$log.rc"; } 2>&1 | tee "$log"
    rc=$(cat "$log.rc")
    # Now and then Mono's Windows Forms can't open the X display that Xvfb serves, or the test
    # host crashes natively as it ends; a run that failed only so is run again (at most three times).
    [ "$rc" != 0 ] && [ $try != 3 ] && grep -q -e "Could not open display" -e "Test host process crashed" "$log" || break
    echo "test.sh: the test host could not open the display or crashed; running the tests once more"
done
rm -f "$log" "$log.rc"
exit "$rc"
