# Sourced by remote.sh and test.sh: with no display, points DISPLAY at Xvfb on :77 and starts it
# unless a running Xvfb holds :77 (a lock or socket left behind by a dead one is removed first).
if [ -z "${DISPLAY:-}" ]; then
    export DISPLAY=:77
    if ! kill -0 $(cat /tmp/.X77-lock 2>/dev/null || echo none) 2>/dev/null; then
        rm -f /tmp/.X77-lock /tmp/.X11-unix/X77
        (Xvfb :77 -screen 0 1024x768x24 >/dev/null 2>&1 &)
        for _ in $(seq 50); do [ -e /tmp/.X11-unix/X77 ] && break; sleep 0.2; done
    fi
fi
