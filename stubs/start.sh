#!/usr/bin/env bash
# Builds AMDPconfig, lays out in its output folder what the Windows host holds (the print client's
# installed config, the config beside the program, the printer port's registry key), each only
# where missing, and starts it inside a private network namespace with only loopback up, so the
# print server it derives (127.0.0.232) is this machine. Run as root on the DISPLAY given
# (xvfb-run -a stubs/start.sh where there is none).
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/../src/AMDPconfig.vbproj"
cd "$here/../src/bin/Debug/net48"
sample="$here/AMDP Print Client.exe.config"
dir="C:/Program Files (x86)/Fuji Xerox (Hong Kong) Ltd/AMDP Print Client"
installed="$dir/AMDP Print Client.exe.config"
mkdir -p "$dir"
[ -e "$installed" ] || cp "$sample" "$installed"
[ -e "${installed//\//\\}" ] || ln -s "$installed" "${installed//\//\\}"
[ -e "AMDP Print Client.exe.xml" ] || cp "$sample" "AMDP Print Client.exe.xml"
csharp -e 'var key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"SYSTEM\ControlSet001\Control\Print\Monitors\Standard TCP/IP Port\Ports\FXPrintPort");
if (key.GetValue("HostName") == null) key.SetValue("HostName", "127.0.0.1");
key.Close();'
exec unshare -n sh -c 'ip link set lo up && MONO_IOMAP=all exec mono AMDPconfig.exe'
