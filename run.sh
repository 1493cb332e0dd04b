#!/usr/bin/env bash
# Builds and runs ftPhotometer on Debian under Mono, as root:
#   bash run.sh test    installs what it needs, starts the stand-ins, builds and runs the tests
#   bash run.sh start   the same up to the build, then starts the program (on $DISPLAY, else on Xvfb)
set -eu
cd "$(dirname "$0")"
need=""
for p in mono-devel libmono-system-windows-forms4.0-cil libgdiplus xvfb xauth; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
bash stubs/start.sh
export MONO_IOMAP=all
case "${1:-}" in
  test)
    dotnet build tests/ftPhotometer.Tests.vbproj -c Release -nologo -v q
    cd tests/bin/Release/net48
    status=0
    xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe ftPhotometer.Tests.dll -noappdomain -parallel none -xml results.xml || status=$?
    python3 -c "import xml.etree.ElementTree as E; a = E.parse('results.xml').find('assembly'); print(a.get('passed'), 'passed,', int(a.get('failed')) + int(a.get('errors')), 'failed')"
    exit $status ;;
  start)
    dotnet build src/ftPhotometer.vbproj -c Release -nologo -v q
    cd src/bin/Release/net48
    if [ -n "${DISPLAY:-}" ]; then exec mono ftPhotometer.exe; fi
    exec xvfb-run -a -s "-screen 0 1280x1024x24" mono ftPhotometer.exe ;;
  *)
    echo "usage: bash run.sh test|start" >&2
    exit 2 ;;
esac
