# Stand-in for the Windows host that TalraRa and Unin run on, for Mono on Linux. Source it:
#   . stubs/windows-host.sh
# - SystemDrive: a folder standing in for the system drive, with Windows/system32/drivers inside
#   (default: $HOME/.windows-drive, or the folder already named by SYSTEMDRIVE_DIR).
# - The registry keys every Windows has, made in Mono's registry (a folder per key: HKCU under
#   ~/.mono/registry, the other hives under /etc/mono/registry).
# - The reg.exe stand-in (stubs/reg) first on PATH.
stubs_dir=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
export SystemDrive="${SYSTEMDRIVE_DIR:-$HOME/.windows-drive}"
mkdir -p "$SystemDrive/Windows/system32/drivers"
for key in software/microsoft/windows/currentversion/run software/microsoft/windows/currentversion/runonce; do
    mkdir -p "$HOME/.mono/registry/CurrentUser/$key" "/etc/mono/registry/LocalMachine/$key"
done
mkdir -p "/etc/mono/registry/LocalMachine/software/microsoft/windows/currentversion/uninstall" \
    "/etc/mono/registry/ClassesRoot/*/shell" "/etc/mono/registry/ClassesRoot/folder/shell"
export PATH="$stubs_dir/reg/path:$PATH"
export MONO_IOMAP=all
