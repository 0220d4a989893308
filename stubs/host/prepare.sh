# Stand-in for the Windows host the program starts on (sourced by bash: stubs/start, tests/run):
# %APPDATA%, the registry values every Windows host has and Form1_Load reads (never a
# registration or trial value), a sound device (ALSA's null device), the desktop's "open with"
# (xdg-open) and the default browser ($BROWSER), and Mono's mapping of "\" paths.
# WEBCHECKM_FRESH=1 gives a fresh temporary profile (HOME, APPDATA, registry), as tests/run uses.
_wc_host=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
_wc_root=$(cd "$_wc_host/../.." && pwd)

if [ "${WEBCHECKM_FRESH:-}" = 1 ]; then
    HOME=$(mktemp -d "${TMPDIR:-/tmp}/webcheckm.XXXXXX")
    export HOME APPDATA="$HOME/AppData/Roaming" MONO_REGISTRY_PATH="$HOME/registry"
else
    export APPDATA="${APPDATA:-$HOME/.webcheckm-appdata}"
    export MONO_REGISTRY_PATH="${MONO_REGISTRY_PATH:-$HOME/.webcheckm-registry}"
fi
mkdir -p "$APPDATA"
# Mono's SpecialFolder.ApplicationData is $XDG_CONFIG_HOME; on Windows it is %APPDATA%.
export XDG_CONFIG_HOME="$APPDATA"
export MONO_IOMAP=all
# No X input method here: Mono's XIM path crashes on the first key without one.
export MONO_WINFORMS_XIM_STYLE=disabled
# A Japanese Windows host: dates, weekday names and numbers in ja-JP.
export LANG=ja_JP.UTF-8
export FONTCONFIG_FILE="$_wc_host/fonts.conf"
export ALSA_CONFIG_PATH="$_wc_host/asound.conf"
export PATH="$_wc_host/opener:$PATH"
export BROWSER="$_wc_host/opener/browser"
export WEBCHECKM_OPEN_LOG="${WEBCHECKM_OPEN_LOG:-$APPDATA/opened.log}"

# Mono's registry: a folder per key (lower case), its values in values.xml.
_wc_xml() { printf '%s' "$1" | sed -e 's/&/\&amp;/g' -e 's/</\&lt;/g' -e 's/>/\&gt;/g' -e 's/"/\&quot;/g'; }
_wc_values() {   # key folder, then name type value ...
    local dir="$1"; shift
    mkdir -p "$dir"
    {
        echo "<values>"
        while [ $# -ge 3 ]; do
            printf '<value name="%s"\ntype="%s">%s</value>\n' "$1" "$2" "$(_wc_xml "$3")"
            shift 3
        done
        echo "</values>"
    } > "$dir/values.xml"
}

# HKLM\SOFTWARE\Microsoft\Windows NT\CurrentVersion, from this machine's release.
_wc_name=$( . /etc/os-release 2>/dev/null; echo "${NAME:-$(uname -s)}")
_wc_disp=$( . /etc/os-release 2>/dev/null; echo "${VERSION:-$(uname -r)}")
_wc_ver=$(cat /etc/debian_version 2>/dev/null)
case "$_wc_ver" in [0-9]*) ;; *) _wc_ver=$( . /etc/os-release 2>/dev/null; echo "$VERSION_ID");; esac
_wc_build=$(echo "$_wc_ver" | sed -n 's/^\([0-9][0-9]*\).*/\1/p')
_wc_ubr=$(echo "$_wc_ver" | sed -n 's/^[0-9][0-9]*\.\([0-9][0-9]*\).*/\1/p')
_wc_values "$MONO_REGISTRY_PATH/LocalMachine/software/microsoft/windows nt/currentversion" \
    ProductName string "$_wc_name" CurrentBuild string "${_wc_build:-0}" \
    DisplayVersion string "$_wc_disp" UBR int "${_wc_ubr:-0}"

# The WebView2 runtime key (64-bit process: WOW6432Node), set to the WebView2 stand-in's version.
_wc_wv=$(sed -n 's:.*<AssemblyVersion>\(.*\)</AssemblyVersion>.*:\1:p; s:.*<Version>\(.*\)</Version>.*:\1:p' \
    "$_wc_root/stubs/WebView2/WebView2.vbproj" 2>/dev/null | head -1)
_wc_wv=${_wc_wv:-1.0.0.0}
while [ "$(echo "$_wc_wv" | tr -cd . | wc -c)" -lt 3 ]; do _wc_wv="$_wc_wv.0"; done
_wc_values "$MONO_REGISTRY_PATH/LocalMachine/software/wow6432node/microsoft/edgeupdate/clients/{f3017226-fe2a-4295-8bdf-00c3a9a7e4c5}" \
    pv string "$_wc_wv"

# HKCU\Software\Microsoft\Windows\CurrentVersion\Run exists (its values stay the program's).
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run"

unset _wc_host _wc_root _wc_name _wc_disp _wc_ver _wc_build _wc_ubr _wc_wv
unset -f _wc_xml _wc_values
