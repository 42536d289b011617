# Sourced by the start and by the test command: builds the Windows host stand-in, points Mono's
# user32, dwmapi.dll and gdi32.dll at it in ~/.mono/config (the rest of that file stays), creates
# the registry keys that a fresh Mono registry lacks, and puts stubs/ first on PATH.
stubs=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
make -s -C "$stubs"
mkdir -p ~/.mono
[ -f ~/.mono/config ] || printf '<configuration>\n</configuration>\n' > ~/.mono/config
sed -i '/libwinhost\.so/d' ~/.mono/config
for dll in user32 dwmapi.dll i:gdi32.dll; do
  sed -i "s|</configuration>|  <dllmap dll=\"$dll\" target=\"$stubs/libwinhost.so\"/>\n</configuration>|" ~/.mono/config
done
"$stubs/winhost" setup
export PATH="$stubs:$PATH"
