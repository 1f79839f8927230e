<?php
// Sample script for the Homegear stand-in server: it only logs that it ran.
