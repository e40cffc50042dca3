#!/bin/bash
# Builds all the projects and runs the tests under Mono on a virtual display, against the MariaDB
# that install.sh started.
set -e
cd "$(dirname "$0")"
dotnet build FalconDda.slnx
xvfb-run -a mono "$(dotnet nuget locals global-packages -l | cut -d' ' -f2)xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    tests/FalconDda.Tests/bin/Debug/net48/FalconDda.Tests.dll -parallel none -noshadow
