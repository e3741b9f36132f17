#!/bin/bash
# Builds everything, starts the database stand-in and runs every test assembly under Mono and Xvfb.
# Ends with the line "N passed, N failed".
cd "$(dirname "$0")"
export MONO_IOMAP=all
./build.sh || exit 1
[ -f stubs/sqlserver/start.sh ] && { bash stubs/sqlserver/start.sh || exit 1; }
log=$(mktemp)
# No AppDomains: in one, GetEntryAssembly() is Nothing and clsIniFile cannot find the INI files.
# In the Japanese locale and with fonts.conf, as the README's start commands run the programs.
LANG=ja_JP.UTF-8 FONTCONFIG_FILE=$PWD/fonts.conf timeout 1800 xvfb-run -a mono out/tests/xunit.console.exe $(ls out/tests/*.Tests.dll) -parallel none -noappdomain 2>&1 | tee "$log"
read total failed skipped errors < <(grep -oE 'Total: +[0-9]+, Errors: +[0-9]+, Failed: +[0-9]+, Skipped: +[0-9]+' "$log" |
  awk -F'[:,] *' '{t+=$2; e+=$4; f+=$6; s+=$8} END {print t+0, f+0, s+0, e+0}')
rm -f "$log"
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
# The summary decides (Mono may crash on exit after printing it); no summary means no pass.
[ "$((failed + errors))" -eq 0 ] && [ "$total" -gt 0 ]
