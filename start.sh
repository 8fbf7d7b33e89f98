#!/usr/bin/env bash
# Starts Obberen Accounting as a user runs it: PostgreSQL and the SQL Server stand-in, the service
# stand-ins, then the program under Mono (under Xvfb when there is no display). The first run writes
# a server setting, in clServerSet's own file, that points at the stand-in on this machine.
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all
# The desktop's stand-ins (stubs/desktop): the opener that an exported report is handed to, and Windows'
# Calculator, regional settings and Explorer.
export PATH="$PWD/stubs/desktop:$PATH"
# Debian's Hunspell dictionaries, which the spell checker's stand-in reads (stubs/C1).
dicts="hunspell-en-gb hunspell-en-us hunspell-en-au hunspell-en-ca"
dpkg -s $dicts >/dev/null 2>&1 || { apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $dicts >/dev/null; }
bash stubs/sqlserver/start.sh
bash stubs/services/start.sh
dotnet build 002_NorreLioMelroNor/src/NorreLioMelroNor.vbproj -nologo -v q
cd 002_NorreLioMelroNor/src/bin/Debug/net48
[ -f "$HOME/.config/Obberen/BusServSet23.xml" ] || csharp -r:PallComLibSt.dll -e '
  var s = new NorreLio.Obberen.Common.Settings.clServerSet(NorreLio.Obberen.Common.Settings.clServerSet.ObberenApplication.Business2023);
  var d = new NorreLio.Obberen.Common.Settings.clServerSetDT();
  d.ServerName = "Local"; d.ServerLocation = "127.0.0.1"; d.Port = '"${SQLSTUB_PORT:-1433}"'; d.UserName = "sa";
  d.Password = "<sa-password>"; d.ActiveServer = true; s.Add(d); s.SaveSettings();'
if [ -n "${DISPLAY:-}" ]; then exec mono NorreLioMelroNor.exe; else exec xvfb-run -a mono NorreLioMelroNor.exe; fi
