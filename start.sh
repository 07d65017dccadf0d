#!/usr/bin/env bash
# Starts the SQL Server stand-in on 127.0.0.1:1433 (if nothing listens there yet) and the program.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all LANG=en_US.UTF-8 DOTNET_NOLOGO=1
dotnet build stubs/SqlServer/SqlServer.vbproj -c Release -o stubs/SqlServer/bin -nologo -v q
dotnet build src/Apotek.vbproj -nologo -v q
if ! (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; then
  mkdir -p ~/.apotek-data
  dotnet stubs/SqlServer/bin/SqlServer.dll --port 1433 --data ~/.apotek-data --schema src/Database/Apotek.sql &
  for i in $(seq 100); do (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null && break; sleep 0.1; done
fi
if [ -n "${DISPLAY:-}" ]; then
  mono src/bin/Debug/Apotek.exe
else
  xvfb-run -a -s "-screen 0 1280x1024x24" mono src/bin/Debug/Apotek.exe
fi
