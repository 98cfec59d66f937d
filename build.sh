#!/usr/bin/env bash
# Builds every part, stand-in and test project (build.proj), then runs all tests under Mono.
# Prints one line "N passed, N failed" and exits non-zero when a test fails.
set -e
cd "$(dirname "$0")"
source stubs/env.sh
dotnet build build.proj -nologo -v q -clp:ErrorsOnly
runner=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
dlls=$(ls tests/*/bin/Debug/net48/*.Tests.dll 2>/dev/null || true)
[ -n "$dlls" ] || { echo "0 passed, 0 failed"; exit 0; }
# The install step of the README: the add-in's data files are found through the engine's App Paths entry.
mono bin/reg.exe add "HKLM\Software\Microsoft\Windows\CurrentVersion\App Paths\beltavik.exe" /v Path /d "$PWD/bin/" >/dev/null
# SMTP sink for the tests (stubs/SmtpSink): 127.0.0.1:2525, each message a file in $SMTP_SINK_DIR.
export SMTP_SINK_DIR=${SMTP_SINK_DIR:-/tmp/smtp-sink}
mono bin/SmtpSink.exe & sink=$!
trap 'kill $sink 2>/dev/null || true' EXIT
for i in $(seq 50); do (echo >/dev/tcp/127.0.0.1/2525) 2>/dev/null && break; sleep 0.1; done
results=$(mktemp -u --suffix=.xml)
xvfb-run -a mono "$runner" $dlls -noshadow -xml $results || true
[ -f $results ] || { echo "0 passed, 1 failed"; exit 1; }
read passed failed < <(grep -o '<assembly [^>]*' $results | awk '{ match($0, / passed="[0-9]+"/); p += substr($0, RSTART+9, RLENGTH-10); match($0, / failed="[0-9]+"/); f += substr($0, RSTART+9, RLENGTH-10) } END { print p+0, f+0 }')
failed=$((failed + $(grep -c '<error ' $results || true)))
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
