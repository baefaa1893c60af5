#!/bin/bash
# Installs and builds (setup.sh), starts the stand-ins (services.sh), runs the tests under Mono and Xvfb.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
bash scripts/services.sh fresh
export MONO_IOMAP=all
# the machine's regional format, as a Windows machine's region is: India (Mono takes its culture, en-IN, from these)
export LANG=en_IN.UTF-8 LC_ALL=en_IN.UTF-8
# the tests' desktop: a document the program opens is recorded, not shown
export PATH="$PWD/tests/desktop:$PATH"
# the user's Desktop folder, as a Windows user has one: Mono's file dialogs fall back to it when the folder they
# last used is gone
mkdir -p "$HOME/Desktop"
RUNNER=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
OUT=tests/MiveZa.Tests/bin/Release/net48
rm -f /tmp/miveza-tests.xml
LOG=/tmp/miveza-run.log
set +e
# the tests run in the runner's own domain; the GC's young generation is large enough that it runs between tests (where
# Ui.FreeGarbage runs it), not in the middle of one. The run stops 30 s after the report is written, or after an hour,
# or 5 s after Mono reports a native crash (it then hangs in its crash report): test.sh then fails and names the test
# that was running
export MONO_GC_PARAMS=nursery-size=256m
setsid xvfb-run -a -s "-screen 0 1600x1000x24" mono "$RUNNER" "$OUT/MiveZa.Tests.exe" -noshadow -noappdomain -parallel none -verbose -xml /tmp/miveza-tests.xml "$@" >$LOG 2>&1 &
RUN=$!
tail -f --pid=$RUN $LOG &
TAIL=$!
DIED=
for i in $(seq 720); do
    kill -0 $RUN 2>/dev/null || break
    [ -s /tmp/miveza-tests.xml ] && { sleep 30; break; }
    grep -qE "Native Crash Reporting|^Got a SIG|^Assertion at" $LOG && { DIED=1; sleep 5; break; }
    sleep 5
done
kill -9 -- -$RUN 2>/dev/null
wait $RUN $TAIL
set -e
if [ -n "$DIED" ] || [ ! -s /tmp/miveza-tests.xml ]; then
    TEST=$(grep -oE '[^ ]+ \[STARTING\]$' $LOG | tail -1 | cut -d' ' -f1)
    echo "test.sh: the test runner died${DIED:+ in native code} without its report, in ${TEST:-no test}" >&2
    exit 1
fi
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse('/tmp/miveza-tests.xml').getroot().find('assembly')
passed, failed = int(a.get('passed')), int(a.get('failed')) + int(a.get('errors', '0'))
print(f"{passed} passed, {failed} failed, {a.get('skipped')} skipped")
sys.exit(1 if failed or passed == 0 else 0)
PY
