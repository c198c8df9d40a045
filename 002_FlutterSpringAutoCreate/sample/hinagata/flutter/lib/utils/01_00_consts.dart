class Consts {
  static const String webUrl = '¡{flutter_own_web_url}¡';
}

class CommUtils {
  static String chgToString(dynamic value) => value == null ? '' : value.toString();
}
