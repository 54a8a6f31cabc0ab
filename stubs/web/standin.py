#!/usr/bin/env python3
# Local stand-in for the web services CyteTec and the program call: image, file, text and PDF
# hosts, page archive/capture services, ezgif and the GitHub release feed read by GithubAppUpdate.
# It is an HTTP proxy on 127.0.0.1 (plain http with absolute URLs, https through CONNECT with TLS
# ended here, using per-host certificates from a local CA it makes under its data folder) and also
# answers direct requests by their Host header. What each host does comes from rules/*.json:
# uploads are kept and served back at the links it answers with.
# It never contacts an outside address: a host without a rule answers 404.
import argparse, html.parser, json, mimetypes, os, re, secrets, ssl
import struct, subprocess, sys, tempfile, threading, time, urllib.parse, zlib
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

HERE = os.path.dirname(os.path.abspath(__file__))
DATA = os.environ.get('STANDIN_DATA') or os.path.join(HERE, '.data')
RULES = os.environ.get('STANDIN_RULES') or os.path.join(HERE, 'rules')
RELEASES = os.environ.get('STANDIN_RELEASES') or os.path.join(HERE, 'releases')

# ---------------------------------------------------------------- certificates

def ssl_run(*args, data=None):
    subprocess.run(['openssl'] + list(args), input=data, check=True,
                   stdout=subprocess.DEVNULL, stderr=subprocess.PIPE)

def make_ca():
    """Creates the local CA (ca.crt / ca.key) and the key shared by all host certificates."""
    d = DATA
    os.makedirs(os.path.join(d, 'hosts'), exist_ok=True)
    crt, key = os.path.join(d, 'ca.crt'), os.path.join(d, 'ca.key')
    if not os.path.exists(crt):
        ssl_run('req', '-x509', '-newkey', 'rsa:2048', '-nodes', '-sha256', '-days', '3650',
                '-keyout', key, '-out', crt, '-subj', '/CN=Stand-in Local CA %s/O=stubs-web' % secrets.token_hex(4),  # own name: stores key by subject
                '-addext', 'basicConstraints=critical,CA:TRUE',
                '-addext', 'keyUsage=critical,keyCertSign,cRLSign')
    if not os.path.exists(os.path.join(d, 'host.key')):
        ssl_run('genrsa', '-out', os.path.join(d, 'host.key'), '2048')
    return crt

CERT_LOCK = threading.Lock()
CONTEXTS = {}

def host_context(host):
    """An SSLContext with a certificate for host, signed by the local CA (made once, kept on disk)."""
    with CERT_LOCK:
        if host in CONTEXTS:
            return CONTEXTS[host]
        d = DATA
        make_ca()
        safe = re.sub(r'[^A-Za-z0-9._-]', '_', host)
        crt = os.path.join(d, 'hosts', safe + '.crt')
        if not os.path.exists(crt):
            is_ip = re.fullmatch(r'[0-9.]+|[0-9a-fA-F:]+', host) is not None
            with tempfile.TemporaryDirectory() as t:
                ext, csr = os.path.join(t, 'ext.cnf'), os.path.join(t, 'host.csr')
                with open(ext, 'w') as f:
                    f.write('subjectAltName=%s:%s\nbasicConstraints=CA:FALSE\n'
                            'keyUsage=critical,digitalSignature,keyEncipherment\n'
                            'extendedKeyUsage=serverAuth\n' % ('IP' if is_ip else 'DNS', host))
                ssl_run('req', '-new', '-key', os.path.join(d, 'host.key'), '-subj', '/CN=' + host[:64],
                        '-out', csr)
                ssl_run('x509', '-req', '-in', csr, '-CA', os.path.join(d, 'ca.crt'), '-CAkey',
                        os.path.join(d, 'ca.key'), '-set_serial', '0x' + secrets.token_hex(12),
                        '-days', '800', '-sha256', '-extfile', ext, '-out', crt + '.tmp')
            os.replace(crt + '.tmp', crt)
        ctx = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
        ctx.minimum_version = ssl.TLSVersion.TLSv1
        try:
            ctx.set_ciphers('DEFAULT:@SECLEVEL=0')
        except ssl.SSLError:
            pass
        ctx.load_cert_chain(crt, os.path.join(d, 'host.key'))
        CONTEXTS[host] = ctx
        return ctx

# ---------------------------------------------------------------- stored items

def item_dir(iid):
    return os.path.join(DATA, 'items', re.sub(r'[^A-Za-z0-9_-]', '', iid) or '_')

def store_item(data, name, ctype=None):
    iid = secrets.token_hex(6)
    d = item_dir(iid)
    os.makedirs(d)
    with open(os.path.join(d, 'data'), 'wb') as f:
        f.write(data)
    meta = {'id': iid, 'name': name or 'upload.bin', 'size': len(data),
            'content_type': ctype or guess_type(name, data), 'time': time.time()}
    with open(os.path.join(d, 'meta.json'), 'w') as f:
        json.dump(meta, f)
    return meta

def load_item(iid):
    d = item_dir(iid)
    try:
        with open(os.path.join(d, 'meta.json')) as f:
            meta = json.load(f)
        with open(os.path.join(d, 'data'), 'rb') as f:
            return meta, f.read()
    except OSError:
        return None, None

def guess_type(name, data):
    t = mimetypes.guess_type(name or '')[0]
    if t and not (name or '').endswith('.bin'):
        return t
    for magic, t in ((b'\x89PNG', 'image/png'), (b'\xff\xd8', 'image/jpeg'), (b'GIF8', 'image/gif'),
                     (b'%PDF', 'application/pdf'), (b'PK\x03\x04', 'application/zip'), (b'BM', 'image/bmp'),
                     (b'\x1aE\xdf\xa3', 'video/webm'), (b'<!doctype html', 'text/html; charset=utf-8'),
                     (b'<html', 'text/html; charset=utf-8')):
        if data[:512].lstrip().lower().startswith(magic.lower()):
            return t
    if data[4:8] == b'ftyp':
        return 'video/mp4'
    try:
        data[:4096].decode('utf-8')
        return 'text/plain; charset=utf-8'
    except UnicodeDecodeError:
        return 'application/octet-stream'

# ---------------------------------------------------------------- request bodies

def header_params(value):
    """'form-data; name="a"; filename="b"' -> ('form-data', {'name': 'a', 'filename': 'b'})"""
    parts = re.findall(r'''(?:[^;"]|"(?:\\.|[^"])*")+''', value or '')
    main, params = (parts[0].strip().lower() if parts else ''), {}
    for p in parts[1:]:
        if '=' in p:
            k, v = p.split('=', 1)
            k, v = k.strip().lower(), v.strip()
            if v.startswith('"') and v.endswith('"'):
                v = re.sub(r'\\(.)', r'\1', v[1:-1])
            if k.endswith('*'):
                k, v = k[:-1], urllib.parse.unquote(v.split("'", 2)[-1])
            params[k] = v
    return main, params

def parse_body(ctype, body, query):
    """Returns (fields dict, files list of (field, filename, content_type, bytes), kind)."""
    fields = dict(urllib.parse.parse_qsl(query, keep_blank_values=True))
    files, main, params = [], *header_params(ctype)
    if main.startswith('multipart/') and params.get('boundary'):
        sep = b'--' + params['boundary'].encode()
        for chunk in body.split(sep)[1:]:
            if chunk.startswith(b'--'):
                break
            head, _, content = chunk.lstrip(b'\r\n').partition(b'\r\n\r\n')
            if content.endswith(b'\r\n'):
                content = content[:-2]
            hdrs = {}
            for line in head.decode('utf-8', 'replace').split('\r\n'):
                if ':' in line:
                    k, v = line.split(':', 1)
                    hdrs[k.strip().lower()] = v.strip()
            _, disp = header_params(hdrs.get('content-disposition', ''))
            name = disp.get('name', '')
            if 'filename' in disp:
                files.append((name, disp['filename'], hdrs.get('content-type'), content))
            else:
                fields[name] = content.decode('utf-8', 'replace')
        return fields, files, 'multipart'
    if main == 'application/x-www-form-urlencoded':
        form = urllib.parse.parse_qsl(body.decode('utf-8', 'replace'), keep_blank_values=True)
        fields.update(form)
        return fields, [(k, None, None, v.encode()) for k, v in form], 'form'
    if 'json' in main or (body[:1] in (b'{', b'[') and not main.startswith(('text/', 'image/'))):
        try:
            doc = json.loads(body.decode('utf-8'))
            if isinstance(doc, dict):
                for k, v in doc.items():
                    fields[k] = v if isinstance(v, str) else json.dumps(v)
            return fields, [], 'json'
        except ValueError:
            pass
    return fields, [], 'raw'

def pick_upload(rule, fields, files, kind, body, ctype):
    """What a store rule keeps: (bytes, file name or None, content type or None)."""
    want = rule.get('field')
    if want and want not in ('{rest}', '@path'):
        for f, fn, ct, data in files:
            if f == want:
                return data, fn, ct
        if want in fields:
            return fields[want].encode('utf-8'), None, None
    if kind == 'multipart':
        for f, fn, ct, data in files:
            return data, fn, ct
        vals = list(fields.values())
        longs = [v for v in vals if len(v) >= 64 or '\n' in v]
        if longs or vals:
            return (longs or [max(vals, key=len)])[0].encode('utf-8'), None, None
    if kind == 'form' and files:
        return files[0][3], None, None
    return body, None, (ctype or None) if kind == 'raw' and not ctype.startswith('application/x-www') else None

# ---------------------------------------------------------------- conversions

class TextOf(html.parser.HTMLParser):
    """The visible text of a page: no script/style, a line break at block tags, [image: alt] for pictures."""
    BLOCK = {'p', 'div', 'br', 'li', 'tr', 'h1', 'h2', 'h3', 'h4', 'h5', 'h6', 'title', 'pre', 'table'}
    out, skip = None, 0

    def handle_starttag(self, tag, attrs):
        self.skip += tag in ('script', 'style')
        self.out.append('\n' if tag in self.BLOCK else '[image: %s]' % (dict(attrs).get('alt') or 'picture')
                        if tag == 'img' else '')

    def handle_endtag(self, tag):
        self.skip = max(0, self.skip - (tag in ('script', 'style')))
        self.out.append('\n' if tag in self.BLOCK else '')

    def handle_data(self, d):
        self.out.append('' if self.skip else re.sub(r'\s+', ' ', d))

def visible_text(data, ctype):
    text = re.sub(r'[\x00-\x08\x0b\x0c\x0e-\x1f\x7f]', '', data.decode('utf-8', 'replace'))
    if 'html' in (ctype or '') or re.search(r'<(html|body|p|div|!doctype)\b', text[:2000], re.I):
        p = TextOf()
        p.out = []
        p.feed(text)
        text = ''.join(p.out)
    lines = [l.strip() for l in text.replace('\r', '').split('\n')]
    out = []
    for l in lines:
        if l or (out and out[-1]):
            out.extend([l[i:i + 95] for i in range(0, len(l), 95)] or [''])
    return out or ['']

def image_to(data, fmt):
    p = subprocess.run(['convert', '-', '-depth', '8', fmt + ':-'], input=data, capture_output=True)
    return p.stdout if p.returncode == 0 and p.stdout else None

def to_pdf(parts):
    """A PDF of the parts ((bytes, content type), in order; a PDF alone stays as it is): a picture
    on a page of its size (pixels through ImageMagick), else the visible text, 60 lines a page."""
    if len(parts) == 1 and parts[0][1].startswith('application/pdf'):
        return parts[0][0]
    objs = ['<< /Type /Catalog /Pages 2 0 R >>', None,
            '<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>']
    kids = []

    def page(stream, size, resources):  # streams are latin-1 text, so binary data passes unchanged
        objs.append('<< /Length %d >>\nstream\n%s\nendstream' % (len(stream), stream))
        objs.append('<< /Type /Page /Parent 2 0 R /MediaBox [0 0 %d %d] /Resources %s /Contents %d 0 R >>'
                    % (size + (resources, len(objs))))
        kids.append('%d 0 R' % len(objs))
    for data, ctype in parts:
        ppm = ctype.startswith('image/') and image_to(data, 'ppm') or b''
        head = re.match(rb'P6\s+(\d+)\s+(\d+)\s+255\s', ppm)
        if head:
            w, h = int(head.group(1)), int(head.group(2))
            pixels = zlib.compress(ppm[head.end():head.end() + 3 * w * h]).decode('latin-1')
            objs.append('<< /Type /XObject /Subtype /Image /Width %d /Height %d /ColorSpace /DeviceRGB '
                        '/BitsPerComponent 8 /Filter /FlateDecode /Length %d >>\nstream\n%s\nendstream'
                        % (w, h, len(pixels), pixels))
            page('q %d 0 0 %d 0 0 cm /Im Do Q' % (w, h), (w, h), '<< /XObject << /Im %d 0 R >> >>' % len(objs))
            continue
        lines = visible_text(data, ctype)
        for i in range(0, len(lines), 60):
            esc = [l.encode('cp1252', 'replace').decode('latin-1').replace('\\', '\\\\')
                   .replace('(', '\\(').replace(')', '\\)') for l in lines[i:i + 60]]
            page('BT /F1 10 Tf 12 TL 40 800 Td ' + ' '.join('(%s) Tj T*' % l for l in esc) + ' ET', (595, 842),
                 '<< /Font << /F1 3 0 R >> >>')
    objs[1] = '<< /Type /Pages /Kids [%s] /Count %d >>' % (' '.join(kids), len(kids))
    out, offs = bytearray(b'%PDF-1.4\n'), []
    for n, o in enumerate(objs, 1):
        offs.append(len(out))
        out += ('%d 0 obj\n%s\nendobj\n' % (n, o)).encode('latin-1')
    xref = len(out)
    out += ('xref\n0 %d\n0000000000 65535 f \n' % (len(objs) + 1)).encode()
    out += b''.join(b'%010d 00000 n \n' % o for o in offs)
    out += ('trailer\n<< /Size %d /Root 1 0 R >>\nstartxref\n%d\n%%%%EOF\n' % (len(objs) + 1, xref)).encode()
    return bytes(out)

def to_png(data, ctype):
    """A picture of the page/text: its visible text drawn by ImageMagick."""
    if ctype.startswith('image/png'):
        return data
    if ctype.startswith('image/'):
        got = image_to(data, 'png')
        if got:
            return got
    lines = visible_text(data, ctype)[:80]
    text = '\n'.join(lines).replace('\\', '\\\\').replace('%', '%%')
    p = subprocess.run(['convert', '-size', '800x%d' % (20 + 16 * len(lines)), 'xc:white', '-fill', 'black',
                        '-pointsize', '13', '-annotate', '+10+16', ' ' + text, 'png:-'], capture_output=True, check=True)
    return p.stdout

def to_cut(data, name, start, end):
    """The part of a video from start to end seconds, cut (and encoded again) by ffmpeg."""
    ext = os.path.splitext(name)[1] or '.mp4'
    with tempfile.TemporaryDirectory() as t:
        src, dst = os.path.join(t, 'in' + ext), os.path.join(t, 'out' + ext)
        with open(src, 'wb') as f:
            f.write(data)
        span = ['-ss', str(float(start or 0))] + (['-to', str(float(end))] if end else [])
        subprocess.run(['ffmpeg', '-v', 'error', '-y', '-i', src] + span + [dst],
                       check=True, capture_output=True)
        return read_file(dst)

# ---------------------------------------------------------------- rules and the release feed

RULE_CACHE = {'key': None, 'rules': []}

def load_rules():
    try:
        files = sorted(os.path.join(RULES, f) for f in os.listdir(RULES) if f.endswith('.json'))
    except OSError:
        files = []
    key = [(f, os.path.getmtime(f)) for f in files]
    if key != RULE_CACHE['key']:
        rules = []
        for f in files:
            try:
                with open(f, encoding='utf-8') as fh:
                    got = json.load(fh)
                rules.extend(got if isinstance(got, list) else [got])
            except (OSError, ValueError) as e:
                log('rules file %s skipped: %s' % (f, e))
        RULE_CACHE.update(key=key, rules=rules)
    return RULE_CACHE['rules']

def host_matches(pattern, host):
    pattern = pattern.lower()
    if pattern.startswith('*.'):
        return host == pattern[2:] or host.endswith(pattern[1:])
    return host == pattern

def find_rule(host, method, path):
    best = None
    for r in load_rules():
        if host_matches(r.get('host', ''), host) and r.get('method', method).upper() == method \
                and path.startswith(r.get('path', '/')):
            if best is None or len(r.get('path', '/')) > len(best.get('path', '/')):
                best = r
    return best

def version_key(tag):
    return [int(n) for n in re.findall(r'\d+', tag)] or [-1], tag

def find_dir(parent, name):
    try:
        return next((os.path.join(parent, d) for d in os.listdir(parent) if d.lower() == name.lower()), None)
    except OSError:
        return None

def releases(owner, repo):
    d = find_dir(RELEASES, owner)
    d = d and find_dir(d, repo)
    if not d:
        return []
    owner, repo = os.path.basename(os.path.dirname(d)), os.path.basename(d)  # names as the folders spell them
    out = []
    for tag in sorted(os.listdir(d), key=version_key, reverse=True):
        td = os.path.join(d, tag)
        if not os.path.isdir(td):
            continue
        assets = []
        for a in sorted(os.listdir(td)):
            p = os.path.join(td, a)
            if os.path.isfile(p):
                aid = zlib.crc32(('%s/%s/%s/%s' % (owner, repo, tag, a)).lower().encode())
                assets.append({'id': aid, 'name': a, 'label': '', 'size': os.path.getsize(p),
                               'content_type': mimetypes.guess_type(a)[0] or 'application/octet-stream',
                               'state': 'uploaded', 'download_count': 0,
                               'url': 'https://api.github.com/repos/%s/%s/releases/assets/%d' % (owner, repo, aid),
                               'browser_download_url': 'https://github.com/%s/%s/releases/download/%s/%s'
                                                       % (owner, repo, tag, urllib.parse.quote(a)),
                               'path': p})
        stamp = time.strftime('%Y-%m-%dT%H:%M:%SZ', time.gmtime(os.path.getmtime(td)))
        out.append({'id': zlib.crc32(('%s/%s/%s' % (owner, repo, tag)).lower().encode()), 'tag_name': tag,
                    'name': tag, 'draft': False, 'prerelease': False, 'created_at': stamp, 'published_at': stamp,
                    'html_url': 'https://github.com/%s/%s/releases/tag/%s' % (owner, repo, tag),
                    'body': '', 'assets': assets})
    return out

def public(rel):
    return dict(rel, assets=[{k: v for k, v in a.items() if k != 'path'} for a in rel['assets']])

def read_file(p):
    with open(p, 'rb') as f:
        return f.read()

def download(asset):
    return 200, 'application/octet-stream', read_file(asset['path']), \
        {'Content-Disposition': 'attachment; filename="%s"' % asset['name']}

def github(host, method, path, accept):
    """Release feed answers: (status, content type, bytes, extra headers) or None when not a feed path."""
    if method not in ('GET', 'HEAD'):
        return None
    seg = [urllib.parse.unquote(s) for s in path.strip('/').split('/')]
    j = lambda st, v: (st, 'application/json; charset=utf-8', json.dumps(v, indent=1).encode(), {})
    nf = j(404, {'message': 'Not Found', 'documentation_url': 'https://docs.github.com/rest'})
    if host == 'api.github.com' and len(seg) >= 4 and seg[0] == 'repos' and seg[3] == 'releases':
        rels = releases(seg[1], seg[2])
        rest = seg[4:]
        if not rest:
            return j(200, [public(r) for r in rels])
        if rest == ['latest']:
            return j(200, public(rels[0])) if rels else nf
        if len(rest) == 2 and rest[0] == 'tags':
            return next((j(200, public(r)) for r in rels if r['tag_name'] == rest[1]), nf)
        asset = next((a for r in rels for a in r['assets'] if rest == ['assets', str(a['id'])]), None)
        if asset and 'octet-stream' in (accept or ''):
            return download(asset)
        return j(200, {k: v for k, v in asset.items() if k != 'path'}) if asset else nf
    if host == 'github.com' and len(seg) == 6 and seg[2:4] == ['releases', 'download']:
        asset = next((a for r in releases(seg[0], seg[1]) for a in r['assets'] if [r['tag_name'], a['name']] == seg[4:]),
                     None)
        return download(asset) if asset else (404, 'text/plain', b'Not Found', {})
    return None

# ---------------------------------------------------------------- answering

def fill(value, ctx):
    if isinstance(value, str):
        if value in ('{size}', '{width}', '{height}'):
            return ctx[value[1:-1]]
        if value.startswith('{sent:'):  # whether the field was sent (not empty), e.g. a password
            return bool(ctx['fields'].get(value[6:-1]))
        return re.sub(r'\{(field:[^{}]*|link|id|name|size|ext|host|url|width|height)\}', lambda m: str(
            ctx['fields'].get(m.group(1)[6:], '') if m.group(1).startswith('field:') else ctx.get(m.group(1), '')),
            value)
    if isinstance(value, list):
        return [fill(v, ctx) for v in value]
    if isinstance(value, dict):
        return {k: fill(v, ctx) for k, v in value.items()}
    return value

def serve_item(iid):
    meta, data = load_item(iid)
    if meta is None:
        return 404, 'text/plain', b'Not Found', {}
    return 200, meta['content_type'], data, {'Content-Disposition': 'inline; filename="%s"' % meta['name']}

def dispatch(scheme, host, method, path, query, headers, body):
    """The answer to one request: (status, content type, bytes, extra headers)."""
    m = re.match(r'/standin/([A-Za-z0-9_-]+)(/|$)', path)
    if m and method in ('GET', 'HEAD'):
        return serve_item(m.group(1))
    got = github(host, method, path, headers.get('Accept'))
    if got:
        return got
    rule = find_rule(host, method, path)
    if rule is None:
        return 404, 'text/plain', ('stand-in: no rule for %s %s%s\n' % (method, host, path)).encode(), {}
    ctype = headers.get('Content-Type', '')
    fields, files, kind = parse_body(ctype, body, query)
    action = rule.get('action', 'store')
    if action == 'fetch' and rule.get('or_content') \
            and not re.match(r'\s*https?:/', fields.get(rule.get('field', 'url'), '')):
        action = 'store'  # not an address: the field holds the content itself (e.g. HTML to make a PDF of)
    if action == 'get':
        want = rule.get('field')
        ref = fields.get(want, '') if want else path[len(rule.get('path', '/')):].lstrip('/')
        own = re.search(r'/standin/([A-Za-z0-9_-]+)', ref)  # one of its own links as the id (e.g. a task's)
        iid = own.group(1) if own else ref.split('/')[0]
        if 'body' not in rule:
            return serve_item(iid)
        meta, data = load_item(iid)  # with a body: a reply about the stored item (e.g. a task's status)
        if meta is None:
            return 404, 'text/plain', b'Not Found', {}
    elif action == 'fetch':
        if rule.get('field') in ('{rest}', '@path'):
            url = urllib.parse.unquote(path[len(rule.get('path', '/')):]) + ('?' + query if query else '')
            url = re.sub(r'^(https?):/+', r'\1://', url)  # a client's Uri may have merged the '//'
        else:
            url = fields.get(rule.get('field', 'url'), '')
            found = re.search(r'https?:/+[^\s"\'<>\\]+', url)  # the first address in the value (e.g. a query)
            url = found.group(0) if found else url
        st, sct, data, _ = fetch_local(url)
        if st != 200:
            return 404, 'text/plain', ('stand-in: cannot fetch %r (only what it serves itself)\n' % url).encode(), {}
        name = os.path.basename(urllib.parse.urlsplit(url).path) or 'page.html'
        fields.setdefault('url', url)
    elif action == 'join':  # one PDF, a page per part: the files sent in the field, or the stored items it lists
        want = rule.get('field')
        parts = [(d, ct or guess_type(fn, d)) for f, fn, ct, d in files if f == want] or [
            (d, meta['content_type']) for meta, d in map(load_item, json.loads(fields.get(want) or '[]')) if meta]
        if not parts:
            return 400, 'text/plain', b'stand-in: nothing to join\n', {}
        data, name, sct = to_pdf(parts), 'joined.pdf', 'application/pdf'
    else:
        data, name, sct = pick_upload(rule, fields, files, kind, body, ctype)
        name = name or 'upload.bin'
    if action != 'get':
        conv, sent = rule.get('convert'), sct or guess_type(name, data)
        if conv == 'pdf':
            data, name, sct = to_pdf([(data, sent)]), os.path.splitext(name)[0] + '.pdf', 'application/pdf'
        elif conv == 'png':
            data, name, sct = to_png(data, sent), os.path.splitext(name)[0] + '.png', 'image/png'
        elif conv == 'cut':
            data = to_cut(data, name, fields.get(rule.get('from_field', 'new-start'), '0'),
                          fields.get(rule.get('to_field', 'new-end'), ''))
        meta = store_item(data, rule.get('name') or name, sct)
    port = '' if (scheme, headers.get('_port')) in (('https', 443), ('http', 80)) else ':%s' % headers.get('_port')
    ctx = {'id': meta['id'], 'name': meta['name'], 'size': meta['size'], 'host': host, 'fields': fields,
           'ext': os.path.splitext(meta['name'])[1].lstrip('.'), 'url': fields.get('url', ''), 'width': 0, 'height': 0}
    if data[:4] == b'\x89PNG':  # a picture's size, e.g. for captures
        ctx['width'], ctx['height'] = struct.unpack('>II', data[16:24])
    ctx['link'] = '%s://%s%s/standin/%s/%s' % (scheme, host, port, meta['id'], urllib.parse.quote(meta['name']))
    reply = fill(rule.get('body', {'link': '{link}'}), ctx)
    out = reply.encode('utf-8') if isinstance(reply, str) else json.dumps(reply).encode('utf-8')
    rtype = rule.get('content_type') or ('text/plain; charset=utf-8' if isinstance(reply, str)
                                          else 'application/json; charset=utf-8')
    if rule.get('body') == '{content}':  # the stored (converted) bytes themselves
        out, rtype = data, rule.get('content_type') or meta['content_type']
    extra = {k: str(fill(v, ctx)) for k, v in rule.get('headers', {}).items()}
    return int(rule.get('status', 200)), rtype, out, extra

def fetch_local(url):
    """GET of a URL answered by the stand-in itself (stored items, rule 'get' paths, release assets)."""
    u = urllib.parse.urlsplit(url.strip())
    if u.scheme not in ('http', 'https') or not u.hostname:
        return 404, '', b'', {}
    port = u.port or (443 if u.scheme == 'https' else 80)
    return dispatch(u.scheme, u.hostname.lower(), 'GET', u.path or '/', u.query,
                    {'_port': port, 'Accept': 'application/octet-stream'}, b'')

def log(msg):
    sys.stderr.write('[standin %s] %s\n' % (time.strftime('%H:%M:%S'), msg))
    sys.stderr.flush()

class Handler(BaseHTTPRequestHandler):
    protocol_version = 'HTTP/1.1'
    server_version = 'stand-in/1'
    tls_host = None

    def log_message(self, fmt, *args):
        log('%s %s' % (self.tls_host and 'tls:' + self.tls_host or '', fmt % args))

    def do_CONNECT(self):
        host, _, port = self.path.rpartition(':')
        host = (host or self.path).strip('[]').lower()
        try:
            ctx = host_context(host)
        except (subprocess.CalledProcessError, ssl.SSLError, OSError) as e:
            self.send_error(502, 'no certificate for %s: %s' % (host, e))
            return
        self.send_response(200, 'Connection established')
        self.end_headers()
        try:
            conn = ctx.wrap_socket(self.connection, server_side=True)
        except (ssl.SSLError, OSError) as e:
            log('TLS handshake with client for %s failed: %s' % (host, e))
            self.close_connection = True
            return
        self.connection, self.tls_host, self.tls_port = conn, host, int(port or 443)
        self.rfile, self.wfile = conn.makefile('rb', -1), conn.makefile('wb')  # flushed per answer
        self.close_connection = False

    def answer(self):
        method = self.command
        u = urllib.parse.urlsplit(self.path)
        if self.tls_host:
            scheme, host, port = 'https', self.tls_host, self.tls_port
        elif u.scheme in ('http', 'https') and u.hostname:
            scheme, host, port = u.scheme, u.hostname.lower(), u.port or (443 if u.scheme == 'https' else 80)
        else:
            hh = urllib.parse.urlsplit('//' + (self.headers.get('Host') or '127.0.0.1'))
            scheme, host, port = 'http', (hh.hostname or '127.0.0.1').lower(), hh.port or 80
        body = self.read_body()
        hdrs = {k: v for k, v in self.headers.items()}
        hdrs['_port'] = port
        try:
            st, ctype, data, extra = dispatch(scheme, host, method, u.path or '/', u.query, hdrs, body)
        except Exception as e:  # report it to the client instead of dropping the connection
            log('error: %r' % e)
            st, ctype, data, extra = 500, 'text/plain', ('stand-in error: %r\n' % e).encode(), {}
        rng = re.fullmatch(r'bytes=(\d*)-(\d*)', self.headers.get('Range', '').strip())
        if st == 200 and rng and method == 'GET' and data and rng.group(0) != 'bytes=-':
            a, b = rng.groups()
            a, b = (int(a), min(int(b or len(data) - 1), len(data) - 1)) if a else (len(data) - int(b), len(data) - 1)
            extra['Content-Range'] = 'bytes %d-%d/%d' % (a, b, len(data))
            st, data = 206, data[a:b + 1]
        self.send_response(st)
        self.send_header('Content-Type', ctype)
        self.send_header('Content-Length', str(len(data)))
        self.send_header('Accept-Ranges', 'bytes')
        for k, v in extra.items():
            self.send_header(k, v)
        if self.close_connection:
            self.send_header('Connection', 'close')
        self.end_headers()
        if method != 'HEAD':
            self.wfile.write(data)
        self.wfile.flush()

    def read_body(self):
        if 'chunked' in self.headers.get('Transfer-Encoding', '').lower():
            out = bytearray()
            while True:
                size = int(self.rfile.readline().split(b';')[0].strip() or b'0', 16)
                if size == 0:
                    while self.rfile.readline().strip():
                        pass
                    return bytes(out)
                out += self.rfile.read(size)
                self.rfile.readline()
        n = int(self.headers.get('Content-Length') or 0)
        return self.rfile.read(n) if n else b''

    do_GET = do_POST = do_PUT = do_HEAD = do_DELETE = do_PATCH = do_OPTIONS = answer

def main():
    global DATA
    ap = argparse.ArgumentParser(description='Local stand-in for the web services (see the top comment).')
    ap.add_argument('--port', type=int, default=8888)
    ap.add_argument('--data', help='data folder (default $STANDIN_DATA or stubs/web/.data)')
    ap.add_argument('--make-ca', action='store_true', help='create the local CA, print its path and stop')
    a = ap.parse_args()
    DATA = os.path.abspath(a.data or DATA)
    crt = make_ca()
    if a.make_ca:
        print(crt)
        return
    ThreadingHTTPServer.daemon_threads = True
    srv = ThreadingHTTPServer(('127.0.0.1', a.port), Handler)
    log('listening on 127.0.0.1:%d (data %s, rules %s, releases %s)' % (a.port, DATA, RULES, RELEASES))
    try:
        srv.serve_forever()
    except KeyboardInterrupt:
        pass

if __name__ == '__main__':
    main()
