#!/usr/bin/env bash
# Builds the tests (and through them the program's parts) and runs them under Mono and Xvfb.
# Closing line: "N passed, N failed". Exit code non-zero on any failure.
set -uo pipefail
cd "$(dirname "$0")"
dotnet build Tests.vbproj -nologo -v q -clp:ErrorsOnly || { echo "0 passed, 1 failed"; exit 1; }
runner="$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/nunit.consolerunner/3.16.3/tools/nunit3-console.exe)"
# A copy of the runner of this checkout's own: the program's folder (Application.StartupPath) is the agent's,
# where the program finds its helper GetCsiApp.exe and the files it writes, so checkouts do not share it.
mkdir -p bin/runner && cp -ru "$(dirname "$runner")"/. bin/runner/ && runner="bin/runner/nunit3-console.exe"
# Mono's file dialogs fall back to the Desktop folder and stop with a message box where it is missing.
mkdir -p "$HOME/Desktop"
export MONO_IOMAP=all
out="$(mktemp)"
# The program finds and ends its helper by the process name GetCsiApp (KillGetCSIapp, Timer2_Tick of the TAN check), which
# reaches every such process of the user: runs of other checkouts at the same time killed this run's helper, and the
# form waiting on it closed. Each run gets its own process list (PID namespace with its own /proc) where unshare can
# (under bash: xvfb-run as the namespace's first process never hears Xvfb is ready).
pidns=(); unshare --pid --fork --mount-proc true 2>/dev/null && pidns=(unshare --pid --fork --mount-proc bash -c '"$@"; exit $?' bash)
# Mono's Windows Forms or libgdiplus now and then aborts natively (double free in GdipDeleteRegion or GdipDeleteFont, from
# Mono's own code), and its crash reporter can then hang for good: a run is ended after 30 minutes (a whole run takes a
# few), and one that counted no test (a crash prints "Test Count: 0") is run once more. MONO_DEBUG=no-gdb-backtrace: no debugger is attached to dump it.
export MONO_DEBUG=no-gdb-backtrace
for try in 1 2; do
  timeout -k 30 1800 "${pidns[@]}" xvfb-run -a mono "$runner" bin/Debug/Tests.dll --noresult --labels=Off "$@" | tee "$out"
  rc=${PIPESTATUS[0]}
  grep -q "Test Count: [1-9]" "$out" && break
done
line="$(grep -m1 "Test Count:" "$out")"
passed="$(sed -E 's/.*Passed: ([0-9]+).*/\1/' <<<"$line")"
failed="$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line")"
echo "${passed:-0} passed, ${failed:-1} failed"
[ "$rc" -eq 0 ] && [ "${failed:-1}" -eq 0 ]
