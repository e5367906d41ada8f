#!/usr/bin/env bash
# Builds LabelCanvas with its tests and runs them under Mono, in Xvfb with a window manager (README: "Tests").
set -euo pipefail
cd "$(dirname "$0")"
dotnet build LabelCanvas.Tests.vbproj -c Release -v q -nologo
runner=$(find ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48 -name xunit.console.exe | head -1)
export LANG=ja_JP.UTF-8 MONO_IOMAP=all
# At times libgdiplus aborts with a double free while Mono finalizes the forms' fonts at the end, and Mono's crash
# report then hangs: without a domain of their own the tests' summary is printed before that, and timeout ends it.
xvfb-run -a -s "-screen 0 1280x1024x24" sh -c "openbox >/dev/null 2>&1 & sleep 1; timeout -k 10 600 mono '$runner' bin/Release/LabelCanvas.Tests.dll -parallel none -noappdomain $*"
