#!/usr/bin/env bash
# Builds each program with its test project and runs the tests under Xvfb and Mono.
# Prints the closing line "N passed, N failed" and exits non-zero on a failure.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
passed=0
failed=0
for proj in */tests/*.vbproj; do
    name=$(basename "$proj" .vbproj)
    out=$(dirname "$proj")/bin/Debug/net48
    rm -f "$out/results.xml"
    if dotnet build "$proj" -nologo -v q; then
        xvfb-run -a mono "$runner" "$out/$name.dll" -parallel none -xml "$out/results.xml"
    fi
    counts=$(python3 - "$out/results.xml" <<'PY'
import sys, xml.etree.ElementTree as E
try:
    a = E.parse(sys.argv[1]).getroot().find("assembly")
    print(a.get("passed"), int(a.get("failed")) + int(a.get("errors")))
except Exception:
    print(0, 1)
PY
)
    passed=$((passed + ${counts% *}))
    failed=$((failed + ${counts#* }))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
