#!/usr/bin/env bash
# Builds the solution and runs every test project (*/test) under Mono with xunit.console.exe,
# inside Xvfb for the WinForms tests. Each test project gets its own registry and temp folder.
set -u
cd "$(dirname "$0")"
dotnet build BELSATEC.sln -nologo -v q -clp:ErrorsOnly || exit 1
NUGET="${NUGET_PACKAGES:-$HOME/.nuget/packages}"
RUNNER="$NUGET/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export MONO_IOMAP=all
passed=0; failed=0; rc=0
for asm in */*test*/bin/Debug/*.Tests.dll */*test*/bin/Debug/*.Tests.exe; do
  [ -f "$asm" ] || continue
  work=$(mktemp -d)
  mkdir -p "$work/registry" "$work/temp" "$work/eventlog"
  out=$(MONO_REGISTRY_PATH="$work/registry" MONO_EVENTLOG_TYPE="local:$work/eventlog" temp="$work/temp" \
        xvfb-run -a -s "-screen 0 1024x768x24" mono "$RUNNER" "$asm" -noshadow -parallel none 2>&1)
  code=$?
  echo "$out"
  line=$(echo "$out" | grep -E "Total: [0-9]+" | tail -1)
  if [ -z "$line" ]; then rc=1; failed=$((failed + 1)); continue; fi
  total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  bad=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+), Failed: ([0-9]+).*/\1+\2/')
  bad=$((bad)); skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + total - bad - skipped)); failed=$((failed + bad))
  [ $code -ne 0 ] && rc=1
  rm -rf "$work"
done
echo "$passed passed, $failed failed"
[ $failed -eq 0 ] || rc=1
exit $rc
