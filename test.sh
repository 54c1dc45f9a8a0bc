#!/bin/bash
# Builds the project and runs its tests against a new database; stops what it started.
cd "$(dirname "$0")"
./start.sh || { ./stop.sh; exit 1; }
dotnet test tests/Tests.vbproj
rc=$?
./stop.sh
exit $rc
