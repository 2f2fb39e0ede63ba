#!/bin/bash
# Builds every project of the suite into bin/ and runs the tests under Mono and Xvfb.
# Each test class runs in its own process: the programs keep their state in modules, as each program
# process does, so a class starts from a fresh program state.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Suite.slnx -nologo -v q
export MONO_IOMAP=all
# Mono's file dialog opens in the last folder it kept; one that is gone leaves its Save button dead.
rm -f "$HOME/.mono/mwf_config"
CLASSES=$(grep -l "<Fact" tests/*.vb | xargs grep -hoE "^Public (NotInheritable )?Class \w+" | awk '{print $NF}')
xvfb-run -a bash -c '
  RUNNER="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
  FAILED=0
  for CLASS in '"$(echo $CLASSES)"'; do
    echo "== $CLASS"
    # Mono 6.8 and libgdiplus now and then hang or crash in native code (a timeout, or a signal such as
    # SIGABRT from a heap check in GdipDeleteStringFormat): such a run is ended and the class runs once more.
    # A failed test (exit 1) is not run again.
    timeout 600 mono "$RUNNER" bin/Tests.dll -parallel none -noshadow -class "Tests.$CLASS" \
      || { [ $? -ge 124 ] && timeout 600 mono "$RUNNER" bin/Tests.dll -parallel none -noshadow -class "Tests.$CLASS"; } || FAILED=1
  done
  exit $FAILED'
