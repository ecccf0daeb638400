#!/usr/bin/env bash
# Installs what the project needs (Debian packages; NuGet restores by itself), builds every part
# and runs every test under Mono. Starts Xvfb when no DISPLAY is set. Exits non-zero on a failure.
set -eu
cd "$(dirname "$0")"
packages="mono-complete nginx-light mono-fastcgi-server4 xvfb xauth xdotool fonts-liberation"
if ! dpkg -s $packages >/dev/null 2>&1; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $packages >/dev/null
fi
dotnet build Samples.sln -nologo -v:q
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :77 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb' EXIT
  export DISPLAY=:77
  sleep 2
fi
results=$(mktemp -d)
status=0 i=0
# one runner process per test assembly, run in the runner's own domain: no domain is unloaded
for dll in */tests/*/bin/Debug/net48/*.Tests.dll; do
  i=$((i + 1))
  mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe \
    "$dll" -parallel none -noshadow -appdomains denied -xml "$results/$i.xml" || status=$?
done
cat "$results"/*.xml | grep -o '<assembly [^>]*>' | awk '
  { match($0, / passed="[0-9]+"/); p += substr($0, RSTART + 9, RLENGTH - 10)
    match($0, / failed="[0-9]+"/); f += substr($0, RSTART + 9, RLENGTH - 10)
    match($0, / errors="[0-9]+"/); f += substr($0, RSTART + 9, RLENGTH - 10) }
  END { print p " passed, " f " failed" }'
exit $status
