#!/usr/bin/env bash
# Builds the tests and runs them under Mono on Xvfb, as root, inside a private network namespace
# with loopback up and a veth pair (v0 10.77.0.5/24, its peer up with no address): the print
# server the program derives, 10.77.0.232, is in that namespace and answers nobody. The tests
# keep Mono's registry in a folder of their own.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/AMDPconfig.Tests.vbproj"
cd "$here/bin/Debug/net48"
export MONO_IOMAP=all MONO_REGISTRY_PATH=$(mktemp -d)
exec unshare -n sh -c 'ip link set lo up && ip link add v0 type veth peer name v1 &&
ip addr add 10.77.0.5/24 dev v0 && ip link set v0 up && ip link set v1 up &&
exec xvfb-run -a mono AMDPconfig.Tests.exe'
