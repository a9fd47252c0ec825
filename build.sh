#!/usr/bin/env bash
# Builds Update.exe and its stand-ins and runs them under Mono (Debian 12, as root).
#   bash build.sh test            install, build, start the stand-ins, run the tests
#   bash build.sh start           install, build, start the stand-ins, install Update.exe in the
#                                 main folder (C:\Allerel_Sistemas\Allerel_SistemasGESTOR) and start it there
#   bash build.sh stop            stop the stand-ins
set -euo pipefail
repo=$(cd "$(dirname "$0")" && pwd)
preload=$repo/stubs/winpath/winpath.so

install() {
  if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! dpkg -s gss-ntlmssp python3-pyftpdlib curl >/dev/null 2>&1; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete xvfb xauth imagemagick gss-ntlmssp \
      python3-pyftpdlib ca-certificates openssl gcc curl >/dev/null
  fi
}

build() {
  gcc -shared -fPIC -O2 -o "$preload" "$repo/stubs/winpath/winpath.c" -ldl
  dotnet build "$repo/tests/Update.Tests/Update.Tests.vbproj" --nologo -v q
  dotnet build "$repo/stubs/SuitePrograma/SuitePrograma.vbproj" -c Release --nologo -v q
}

standins() {
  eval "$(bash "$repo/stubs/cloud-setup.sh" | grep '=')"
  export STANDINS_DIR CLOUD_FILES_DIR FTP_DIR CLOUD_DB
  eval "$(bash "$repo/stubs/SqlExpress/start.sh" "$STANDINS_DIR/sqlexpress")"
  bash "$repo/stubs/rundata.sh"
}

# The program's environment as on Windows: C:\ paths through the preload, a user profile with its Desktop.
environment() {
  export LD_PRELOAD=$preload
  export USERPROFILE='C:\Users\'"$(id -un)"
  mkdir -p "/Users/$(id -un)/Desktop"
}

case "${1:-test}" in
  test)
    install; build; standins; environment
    cd "$repo/tests/Update.Tests/bin/Debug/net48"
    xvfb-run -a -s "-screen 0 1400x900x24" mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" Update.Tests.dll
    ;;
  start)
    install; build; standins
    main=/Allerel_Sistemas/Allerel_SistemasGESTOR
    mkdir -p "$main"
    cp -r "$repo"/src/bin/Debug/net48/. "$main"/
    cp "$repo/stubs/SuitePrograma/bin/Release/net48/SuitePrograma.exe" "$main/UpdateBanco.exe"
    environment
    cd "$main"
    if [ -n "${DISPLAY:-}" ]; then mono Update.exe; else xvfb-run -a -s "-screen 0 1400x900x24" mono Update.exe; fi
    ;;
  stop)
    bash "$repo/stubs/cloud-setup.sh" stop
    bash "$repo/stubs/SqlExpress/start.sh" stop
    ;;
esac
