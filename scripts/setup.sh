# Shared by test.sh and run.sh: installs what is missing, and starts or stops the stand-in web service.
export MONO_IOMAP=all
# Under a C locale Mono gives the invariant culture (no HTML templates, prices in ¤): English when none is set.
case "${LC_ALL:-${LANG:-C}}" in C|C.*|POSIX) export LANG=en_US.UTF-8; unset LC_ALL;; esac
missing=""
for p in mono-runtime mono-devel libmono-system-windows-forms4.0-cil libmono-system-windows-forms-datavisualization4.0a-cil libgdiplus xvfb xauth gcc libc6-dev libx11-6 libxres1; do
  dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
  apt-get update -qq >/dev/null && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
# A 32-bit X program for the play-time tracking test (its path is read directly, without Monitor64),
# from the machine's own 32-bit architecture (i386 on amd64, armhf on arm64).
XMESSAGE32=/opt/xmessage32/usr/bin/xmessage
if [ ! -x "$XMESSAGE32" ]; then
  case "$(dpkg --print-architecture)" in arm64) arch32=armhf;; *) arch32=i386;; esac
  dpkg --add-architecture $arch32 && apt-get update -qq >/dev/null &&
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq libxaw7:$arch32 libxmu6:$arch32 libxt6:$arch32 >/dev/null &&
  (cd /tmp && apt-get download -qq x11-utils:$arch32 && dpkg -x x11-utils_*_$arch32.deb /opt/xmessage32)
fi
export XMESSAGE32
with_display() { if [ -n "$DISPLAY" ]; then "$@"; else xvfb-run -a -s "-screen 0 1600x1000x24" "$@"; fi; }
WEB_PID=""
start_webservices() { # $1: the folder of the exe that the stand-in addresses are written beside
  cp stubs/WebServices/webservices.config "$1/" 2>/dev/null || true
  [ -f stubs/WebServices/bin/Debug/WebServices.exe ] || return 0
  (cd stubs/WebServices && exec mono bin/Debug/WebServices.exe 18080 >/tmp/webservices.log 2>&1) & WEB_PID=$!
  for _ in $(seq 50); do (echo > /dev/tcp/127.0.0.1/18080) 2>/dev/null && break; sleep 0.2; done
}
stop_webservices() { if [ -n "$WEB_PID" ]; then kill "$WEB_PID" 2>/dev/null || true; fi; WEB_PID=""; }
