#!/usr/bin/env bash
# Builds every part and runs every test under Mono (a window's tests under Xvfb), with a loopback
# FTP server for the menu upload. Ends with the line "N passed, N failed".
set -u
cd "$(dirname "$0")"
dotnet build OnlineOrderBridge.slnx -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
export MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"

export FTP_TEST_DIR=$(mktemp -d) FTP_TEST_PORT=2121
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p $FTP_TEST_PORT -w -d "$FTP_TEST_DIR" -u bridge -P bridgepw >/dev/null 2>&1 &
ftp_pid=$!
trap 'kill $ftp_pid 2>/dev/null' EXIT

passed=0; failed=0
for dll in 002_PAppOnlineConfiguration/tests/bin/Debug/net48/PAppOnlineConfiguration.Tests.dll \
           003_OnlineOrderProcessing/tests/bin/Debug/net48/OnlineOrderProcessing.Tests.dll; do
  [ -f "$dll" ] || continue
  out=$(xvfb-run -a -s "-screen 0 1024x768x24" mono "$runner" "$dll" -parallel none 2>&1)
  echo "$out"
  summary=$(echo "$out" | grep -oE 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' | tail -1)
  if [ -z "$summary" ]; then failed=$((failed + 1)); continue; fi
  read -r total errors fails skipped < <(echo "$summary" | grep -oE '[0-9]+' | tr '\n' ' ')
  passed=$((passed + total - errors - fails - skipped)); failed=$((failed + errors + fails))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
