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
# The ranking server's stand-in (stubs/RankingServer) runs in the background on 127.0.0.1 as the
# HTTP proxy that the program's requests go through (http_proxy); stopped when this script ends.
ranking() {
  dotnet build "$top/stubs/RankingServer/RankingServer.vbproj" -nologo -v q
  local port="${RANKING_PORT:-8731}"
  mono "$top/stubs/RankingServer/bin/Debug/net48/RankingServer.exe" "$port" "$@" & srv=$!
  trap 'kill $srv 2>/dev/null' EXIT; trap 'exit 143' INT TERM
  for _ in $(seq 50); do (: <"/dev/tcp/127.0.0.1/$port") 2>/dev/null && break; sleep 0.1; done
  export http_proxy="http://127.0.0.1:$port"
}
case "${1:-}" in
  test)
    dotnet build "$top/tests/jalremex.Tests.vbproj" -nologo -v q
    ranking
    runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.22.0/tools/nunit3-console.exe"
    cd "$out" && xvfb-run -a mono "$runner" jalremex.Tests.dll --inprocess --noresult ;;
  start)
    dotnet build "$top/src/jalremex.vbproj" -nologo -v q
    ranking "$out/ranking-scores.txt"   # the scores sent are kept from run to run
    cd "$out"
    if [ -n "${DISPLAY:-}" ]; then mono jalremex.exe; else xvfb-run -a mono jalremex.exe; fi ;;
  *) echo "usage: $0 test|start" >&2; exit 2 ;;
esac
