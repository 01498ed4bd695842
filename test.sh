#!/bin/bash
# Builds everything and runs all tests under Mono, in a virtual X display so that forms can be
# made; ends with "Tests: N passed, N failed".
cd "$(dirname "$0")"
dotnet build SpotwelderPro.sln --disable-build-servers -nologo -v q -clp:ErrorsOnly || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
passed=0
failed=0
# The tests run in a home of their own, so no settings or file dialog state of an earlier run (such
# as a remembered folder that is gone) reach them.
home=$(mktemp -d)
for dll in Garleza/tests/bin/Debug/net48/Garleza.Tests.dll SpotwelderPro/tests/bin/Debug/net48/SpotwelderPro.Tests.dll; do
	[ -f "$dll" ] || continue
	xml=$(mktemp)
	# The runner runs from the tests' folder, so the program finds its components folder there.
	cp "$(dirname "$runner")"/* "$(dirname "$dll")"/
	HOME="$home" MONO_IOMAP=all xvfb-run -a mono "$(dirname "$dll")/xunit.console.exe" "$dll" -noshadow -parallel none -xml "$xml"
	summary=$(grep -o '<assembly [^>]*>' "$xml")
	passed=$((passed + $(echo "$summary" | sed -n 's/.* passed="\([0-9]*\)".*/\1/p')))
	failed=$((failed + $(echo "$summary" | sed -n 's/.* failed="\([0-9]*\)".*/\1/p')))
	errors=$(echo "$summary" | sed -n 's/.* errors="\([0-9]*\)".*/\1/p')
	failed=$((failed + ${errors:-0}))
	rm -f "$xml"
done
echo "Tests: $passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$passed" -gt 0 ]
