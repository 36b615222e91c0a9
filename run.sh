#!/usr/bin/env bash
# ./run.sh test   installs what is needed, builds, and runs the tests under Xvfb
# ./run.sh start  installs what is needed, builds, starts the SQL Server stand-in and the installer
set -euo pipefail
cd "$(dirname "$0")"
raiz=$PWD

instala() {
  local paquetes="mono-complete xvfb xauth unixodbc-dev odbcinst tdsodbc gcc"
  if ! dpkg -s $paquetes >/dev/null 2>&1; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q $paquetes
  fi
  # the "SQL Server" ODBC driver: FreeTDS as its driver, the ConfigDSN stand-in as its setup
  cc -shared -fPIC -Wall -o stubs/odbc/libconfigdsn.so stubs/odbc/configdsn.c -lodbcinst
  local setup="$raiz/stubs/odbc/libconfigdsn.so"
  if ! odbcinst -q -d -n "SQL Server" | grep -qx "Setup=$setup"; then
    printf '[SQL Server]\nDescription=FreeTDS driver with a ConfigDSN stand-in\nDriver=%s\nSetup=%s\n' \
      "$(dpkg -L tdsodbc | grep '/libtdsodbc\.so$' | head -n 1)" "$setup" > stubs/odbc/driver.ini
    odbcinst -i -d -f stubs/odbc/driver.ini
  fi
  dotnet build tests/VisionCredit.Tests.vbproj -nologo -v q
}

export MONO_IOMAP=all PATH="$raiz/stubs:$PATH"
case "${1:-}" in
  test)
    instala
    cd tests/bin/Debug/net48
    xvfb-run -a mono xunit.console.exe VisionCredit.Tests.dll -noshadow
    ;;
  start)
    instala
    mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe --datos stubs/SqlServer/datos &
    trap 'kill $!' EXIT
    sleep 1
    mono src/bin/Debug/net48/VisionCredit.exe
    ;;
  *)
    echo "usage: $0 test|start" >&2
    exit 2
    ;;
esac
