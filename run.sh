#!/usr/bin/env bash
# ./run.sh test  - builds the program, its stand-ins and tests, and runs the tests under Xvfb
# ./run.sh start - builds and starts the program under Xvfb (DISPLAY set: on that display)
set -euo pipefail
top="$(cd "$(dirname "$0")" && pwd)"
out="$top/src/bin/Debug"
# Mono runs Process.Start(URL) only as a program on PATH: the ranking page's address is linked
# to the browser stand-in in a folder of its own.
links="$(mktemp -d)"; mkdir -p "$links/http:/ranking.example/KiTR"
ln -s "$top/stubs/bin/iexplore.exe" "$links/http:/ranking.example/KiTR/KiTR-ranking.php"
export MONO_IOMAP=all PATH="$links:$top/stubs/bin:$PATH"
case "${1:-}" in
  test)
    dotnet build "$top/tests/jalremex.Tests.vbproj" -nologo -v q
    # The runner is copied beside the program, whose Application.StartupPath then holds db/.
    cp -r "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/nunit.consolerunner/3.22.0/tools/. "$out"
    cd "$out" && xvfb-run -a mono nunit3-console.exe jalremex.Tests.dll --inprocess --noresult ;;
  start)
    dotnet build "$top/src/jalremex.vbproj" -nologo -v q
    cd "$out"
    if [ -n "${DISPLAY:-}" ]; then exec mono jalremex.exe; else exec xvfb-run -a mono jalremex.exe; fi ;;
  *) echo "usage: $0 test|start" >&2; exit 2 ;;
esac
