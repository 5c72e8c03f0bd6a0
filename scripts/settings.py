#!/usr/bin/env python3
"""Writes CALRODOR's user settings (My.Settings) for this machine into the user.config that Mono
reads for the given CALRODOR.exe: <XDG_DATA_HOME or ~/.local/share>/CALRODOR/
CALRODOR.exe_Url_<sha1 of "file://" + exe path>/user.config.
Usage: settings.py EXE [KEY=VALUE ...] [--default KEY=VALUE ...]
KEY=VALUE is always written; after --default only when the setting is not there yet."""
import hashlib, os, sys
import xml.etree.ElementTree as ET

exe = os.path.abspath(sys.argv[1])
base = os.environ.get('XDG_DATA_HOME') or os.path.join(os.path.expanduser('~'), '.local', 'share')
folder = os.path.join(base, 'CALRODOR', 'CALRODOR.exe_Url_' + hashlib.sha1(('file://' + exe).encode()).hexdigest())
path = os.path.join(folder, 'user.config')
SECTION = 'CALRODOR.My.MySettings'
if os.path.exists(path):
    tree = ET.parse(path)
else:
    tree = ET.ElementTree(ET.fromstring(
        '<configuration><configSections><sectionGroup name="userSettings" type="System.Configuration.'
        'UserSettingsGroup, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089">'
        '<section name="%s" type="System.Configuration.ClientSettingsSection, System, Version=4.0.0.0, '
        'Culture=neutral, PublicKeyToken=b77a5c561934e089" requirePermission="false" /></sectionGroup>'
        '</configSections><userSettings><%s /></userSettings></configuration>' % (SECTION, SECTION)))
settings = tree.getroot().find('userSettings/' + SECTION)
only_default = False
for arg in sys.argv[2:]:
    if arg == '--default':
        only_default = True
        continue
    key, value = arg.split('=', 1)
    node = settings.find("setting[@name='%s']" % key)
    if only_default and node is not None and (node.findtext('value') or '').strip():
        continue
    if node is None:
        node = ET.SubElement(settings, 'setting', name=key, serializeAs='String')
        ET.SubElement(node, 'value')
    node.find('value').text = value
os.makedirs(folder, exist_ok=True)
tree.write(path, encoding='utf-8', xml_declaration=True)
print('settings written to', path)
