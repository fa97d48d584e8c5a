#!/usr/bin/env bash
# The test command: serves the application on 127.0.0.1:8081 from a folder of links to src/ with a
# fresh database (Schema.sql, Example.sql and tests/Fixture.sql), runs the tests over HTTP and in
# headless Chromium, stops the host and prints "N passed, N failed" last.
set -euo pipefail
here=$(cd "$(dirname "$0")/.." && pwd)
missing=""
command -v sqlite3 >/dev/null || missing="$missing sqlite3"
command -v chromium >/dev/null || missing="$missing chromium"
if [ -n "$missing" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
root=$(mktemp -d)
export ROOT=$root PORT=8081
trap '"$here/start.sh" stop; rm -rf "$root"' EXIT
for f in "$here"/src/* "$here/src/bin" "$here/src/node_modules"; do   # bin/ and node_modules/ come with start.sh
  name=$(basename "$f")
  [ "$name" = App_Data ] || [ -L "$root/$name" ] || ln -s "$f" "$root/$name"
done
mkdir "$root/App_Data"
cat "$here/src/App_Data/Schema.sql" "$here/src/App_Data/Example.sql" "$here/tests/Fixture.sql" | sqlite3 "$root/App_Data/App.db"
"$here/start.sh"
dotnet build "$here/tests/App.Tests.vbproj" -nologo -v q -o "$here/tests/bin/out"
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
export APP_URL=http://127.0.0.1:$PORT APP_DB=$root/App_Data/App.db TMPDIR=$root
mono "$runner" "$here/tests/bin/out/App.Tests.dll" -noshadow -nologo -xml "$root/results.xml" | grep -v '^\s*$' || true
python3 - "$root/results.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find('assembly')
failed = int(a.get('failed')) + int(a.get('errors'))
print('%s passed, %s failed' % (a.get('passed'), failed))
sys.exit(1 if failed or a.get('total') == '0' else 0)
PY
