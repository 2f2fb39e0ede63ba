#!/bin/bash
# Builds every project of the suite into bin/ and runs the tests under Mono and Xvfb.
# Each test class runs in its own process: the programs keep their state in modules, as each program
# process does, so a class starts from a fresh program state.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Suite.slnx -nologo -v q
export MONO_IOMAP=all
CLASSES=$(grep -l "<Fact" tests/*.vb | xargs grep -hoE "^Public (NotInheritable )?Class \w+" | awk '{print $NF}')
xvfb-run -a bash -c '
  RUNNER="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
  FAILED=0
  # Each class starts from the state it sets up: the settings folders shared by all programs (data
  # folder, printer and display settings) are emptied before each run, and so are Mono'"'"'s file dialog
  # settings (it opens in the last folder it kept; one that is gone leaves its Save button dead).
  clean() { rm -rf /usr/share/NSDEV/* "$HOME"/.config/NSDEV/* "$HOME/.mono/mwf_config"; }
  for CLASS in '"$(echo $CLASSES)"'; do
    echo "== $CLASS"
    clean
    # Mono 6.8 and libgdiplus now and then hang or crash in native code (a timeout, or a signal such as
    # SIGABRT from a heap check in GdipDeleteStringFormat): such a run is ended and the class runs once more.
    # A failed test (exit 1) is not run again.
    timeout -k 10 240 mono "$RUNNER" bin/Tests.dll -parallel none -noshadow -class "Tests.$CLASS" \
      || { [ $? -ge 124 ] && clean && timeout -k 10 240 mono "$RUNNER" bin/Tests.dll -parallel none -noshadow -class "Tests.$CLASS"; } || FAILED=1
  done
  exit $FAILED'
