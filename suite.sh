#!/bin/bash
# Builds the suite and runs it or its tests under Mono, with what the parts need:
#   ./suite.sh build            the device stand-in and every project
#   ./suite.sh test [PROJECT]   build, then every test (or one test project's) under Xvfb
#   ./suite.sh start PROGRAM    run a built program (e.g. MillenniumSuite), Xvfb where there is no display
set -e
ROOT="$(cd "$(dirname "$0")" && pwd)"
cd "$ROOT"
export MONO_IOMAP=all
export LD_LIBRARY_PATH="$ROOT/stubs/ftd2xx${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
# Device strings are one byte per character: run under an ISO-8859-1 locale.
export LOCPATH="${LOCPATH:-$HOME/.cache/millsuite-locale}"
[ -d "$LOCPATH/en_US.ISO-8859-1" ] || { mkdir -p "$LOCPATH"; localedef -i en_US -f ISO-8859-1 "$LOCPATH/en_US.ISO-8859-1" || true; }
export LC_ALL=en_US.ISO-8859-1
X="xvfb-run -a"; [ -n "$DISPLAY" ] && X=""

build() {
  if [ -f stubs/ftd2xx/ftd2xx.c ]; then
    gcc -shared -fPIC -O2 -o stubs/ftd2xx/libftd2xx.so.$$ stubs/ftd2xx/ftd2xx.c && mv stubs/ftd2xx/libftd2xx.so.$$ stubs/ftd2xx/libftd2xx.so
  fi
  dotnet build "${1:-MillSuite.slnx}" -nologo -v q
}

case "$1" in
  build) build "$2" ;;
  test) build "$2"; log=$(mktemp)
        set +e; $X dotnet test "${2:-MillSuite.slnx}" --no-build -nologo | tee "$log"; rc=${PIPESTATUS[0]}
        # one closing line for all test projects
        sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\).*/\1 \2/p' "$log" | awk '{f+=$1; p+=$2} END {print p " passed, " f " failed"}'
        rm -f "$log"; exit $rc ;;
  start) exe=$(find "$ROOT" -path '*/bin/Debug/*' -name "$2.exe" -not -path '*/tests/*' | head -1)
         shift 2; cd "$(dirname "$exe")"; exec $X mono "$exe" "$@" ;;
  *) echo "usage: $0 build | test | start PROGRAM [ARGS]"; exit 2 ;;
esac
