#!/bin/sh
# Stand-in station: the before_dwc_startup script a station keeps in Startup; it notes when it ran
date >> "$(dirname "$0")/before_dwc_startup.log"
