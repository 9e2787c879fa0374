#!/usr/bin/env python3
"""Writes the ImageStream entry of a WinForms ImageList into a .resx file, and blank placeholder PNGs.

  imagestream.py FORM.resx IMAGELIST WxH [--depth 32|24] IMAGE.png ...
  imagestream.py FORM.resx IMAGELIST WxH [--depth 32|24] --blank COUNT
  imagestream.py --png WxH OUT.png ...

The entry is what the Windows Forms designer writes: a BinaryFormatter-serialized ImageListStreamer whose
"Data" is "MSFt" + the run-length coded image list stream (ILHEAD, the images as a bitmap four images
wide, the 1-bit mask bitmap). Images of another size are scaled to WxH (nearest pixel).
"""
import base64, os, re, struct, sys, zlib

RESX = '''<?xml version="1.0" encoding="utf-8"?>
<root>
  <resheader name="resmimetype">
    <value>text/microsoft-resx</value>
  </resheader>
  <resheader name="version">
    <value>2.0</value>
  </resheader>
  <resheader name="reader">
    <value>System.Resources.ResXResourceReader, System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value>
  </resheader>
  <resheader name="writer">
    <value>System.Resources.ResXResourceWriter, System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value>
  </resheader>
</root>
'''
WINFORMS = 'System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089'


def read_png(path):
    """Returns (width, height, rows of (r, g, b, a)) of an 8-bit or palette PNG that is not interlaced."""
    data = open(path, 'rb').read()
    if data[:8] != b'\x89PNG\r\n\x1a\n':
        sys.exit(path + ': not a PNG file')
    pos, idat, plte, trns = 8, b'', b'', b''
    while pos < len(data):
        size, kind = struct.unpack('>I4s', data[pos:pos + 8])
        body = data[pos + 8:pos + 8 + size]
        pos += size + 12
        if kind == b'IHDR':
            w, h, depth, ctype, _, _, interlace = struct.unpack('>IIBBBBB', body)
        elif kind == b'PLTE':
            plte = body
        elif kind == b'tRNS':
            trns = body
        elif kind == b'IDAT':
            idat += body
    if interlace or (depth != 8 and ctype != 3):
        sys.exit(path + ': only 8-bit or palette PNGs without interlacing are read')
    channels = {0: 1, 2: 3, 3: 1, 4: 2, 6: 4}[ctype]
    step, stride = max(1, channels * depth // 8), (w * channels * depth + 7) // 8
    raw, prev, rows = zlib.decompress(idat), bytearray(stride), []
    for y in range(h):
        kind, line = raw[y * (stride + 1)], bytearray(raw[y * (stride + 1) + 1:(y + 1) * (stride + 1)])
        for i in range(stride):
            a, b, c = (line[i - step] if i >= step else 0), prev[i], (prev[i - step] if i >= step else 0)
            if kind == 1:
                line[i] = (line[i] + a) & 255
            elif kind == 2:
                line[i] = (line[i] + b) & 255
            elif kind == 3:
                line[i] = (line[i] + (a + b) // 2) & 255
            elif kind == 4:
                p = a + b - c
                line[i] = (line[i] + min((abs(p - a), 0, a), (abs(p - b), 1, b), (abs(p - c), 2, c))[2]) & 255
        prev = line
        if ctype == 3:
            index = [line[x * depth // 8] >> (8 - depth - x * depth % 8) & (1 << depth) - 1 for x in range(w)]
            rows.append([tuple(plte[3 * i:3 * i + 3]) + (trns[i] if i < len(trns) else 255,) for i in index])
        else:
            px = [tuple(line[x * channels:(x + 1) * channels]) for x in range(w)]
            rows.append([{1: (p * 3 + (255,)), 2: (p[:1] * 3 + p[1:]), 3: (p + (255,)), 4: p}[channels] for p in px])
    return w, h, rows


def write_png(path, w, h):
    """Writes a fully transparent w x h PNG."""
    def chunk(kind, body):
        return struct.pack('>I', len(body)) + kind + body + struct.pack('>I', zlib.crc32(kind + body))
    raw = b''.join(b'\0' + bytes(4 * w) for _ in range(h))
    with open(path, 'wb') as f:
        f.write(b'\x89PNG\r\n\x1a\n' + chunk(b'IHDR', struct.pack('>IIBBBBB', w, h, 8, 6, 0, 0, 0))
                + chunk(b'IDAT', zlib.compress(raw, 9)) + chunk(b'IEND', b''))


def bitmap(w, h, bpp, bits, palette=b''):
    """A BMP as ImageList_Write stores it: bfSize holds the header size only."""
    offset = 14 + 40 + len(palette)
    return (struct.pack('<2sIHHI', b'BM', offset, 0, 0, offset)
            + struct.pack('<IiiHHIIiiII', 40, w, h, 1, bpp, 0, len(bits), 0, 0, 0, 0) + palette + bytes(bits))


def image_list_stream(images, cx, cy, depth):
    """ILHEAD, image bitmap and mask bitmap (comctl32's version 0x101 layout: four images a row, bottom-up)."""
    count = len(images)
    width, height = 4 * cx, (count + 3) // 4 * cy
    stride, mask_stride = (width * depth // 8 + 3) & ~3, (width + 31) // 32 * 4
    bits, mask = bytearray(stride * height), bytearray(b'\xff' * mask_stride * height)
    for i, (w, h, rows) in enumerate(images):
        for y in range(cy):
            row = rows[y * h // cy]
            line = height - 1 - (i // 4 * cy + y)
            for x in range(cx):
                r, g, b, a = row[x * w // cx]
                if a:
                    column = i % 4 * cx + x
                    at = line * stride + column * depth // 8
                    bits[at:at + depth // 8] = bytes((b, g, r, a)[:depth // 8])
                    mask[line * mask_stride + column // 8] &= ~(0x80 >> column % 8)
    head = struct.pack('<2sHHHHHHIH4h', b'IL', 0x101, count, count, 4, cx, cy, 0xFFFFFFFF, 0x01 | depth,
                       -1, -1, -1, -1)
    return head + bitmap(width, height, depth, bits) + bitmap(width, height, 1, mask, b'\0\0\0\0\xff\xff\xff\0')


def rle(data):
    """ImageListStreamer's compression: "MSFt", then (run length, byte) pairs."""
    out, i = bytearray(b'MSFt'), 0
    while i < len(data):
        j = i + 1
        while j < len(data) and j - i < 255 and data[j] == data[i]:
            j += 1
        out += bytes((j - i, data[i]))
        i = j
    return bytes(out)


def serialized_streamer(data):
    """BinaryFormatter record stream of an ImageListStreamer with its one member, Data (byte[])."""
    def text(s):
        return bytes((len(s),)) + s.encode()
    return (b'\0' + struct.pack('<iiii', 1, -1, 1, 0)
            + b'\x0c' + struct.pack('<i', 2) + text(WINFORMS)
            + b'\x05' + struct.pack('<i', 1) + text('System.Windows.Forms.ImageListStreamer')
            + struct.pack('<i', 1) + text('Data') + b'\x07\x02' + struct.pack('<i', 2)
            + b'\x09' + struct.pack('<i', 3)
            + b'\x0f' + struct.pack('<ii', 3, len(data)) + b'\x02' + data + b'\x0b')


def write_entry(resx, name, blob):
    """Writes or replaces <data name="NAME.ImageStream"> in the .resx (a new file gets the resx headers)."""
    text = base64.b64encode(blob).decode()
    value = ''.join('\n        ' + text[i:i + 80] for i in range(0, len(text), 80))
    entry = ('  <data name="%s.ImageStream" mimetype="application/x-microsoft.net.object.binary.base64">\n'
             '    <value>%s\n</value>\n  </data>\n' % (name, value))
    content = open(resx, encoding='utf-8-sig', newline='').read() if os.path.exists(resx) else RESX
    newline = '\r\n' if '\r\n' in content else '\n'
    content = content.replace('\r\n', '\n')
    old = re.compile(r'[ \t]*<data name="%s\.ImageStream".*?</data>\n?' % re.escape(name), re.S)
    if old.search(content):
        content = old.sub(lambda m: entry, content)
    else:
        content = content.replace('</root>', entry + '</root>')
    with open(resx, 'w', encoding='utf-8', newline=newline) as f:
        f.write(content)


def main(args):
    depth = 32
    if '--depth' in args:
        at = args.index('--depth')
        depth = int(args[at + 1])
        del args[at:at + 2]
    if len(args) >= 2 and args[0] == '--png':
        w, h = map(int, args[1].split('x'))
        for path in args[2:]:
            write_png(path, w, h)
        return
    if len(args) < 4 or depth not in (24, 32):
        sys.exit(__doc__)
    resx, name, (cx, cy), files = args[0], args[1], map(int, args[2].split('x')), args[3:]
    if files[0] == '--blank':
        images = [(1, 1, [[(0, 0, 0, 0)]])] * int(files[1])
    else:
        images = [read_png(path) for path in files]
    write_entry(resx, name, serialized_streamer(rle(image_list_stream(images, cx, cy, depth))))


if __name__ == '__main__':
    main(sys.argv[1:])
